namespace AppUpdate
{
    partial class AppUpdate
    {
        /// <summary>
        /// Variable del diseñador requerida.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Limpiar los recursos que se estén utilizando.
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
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AppUpdate));
            this.label1 = new System.Windows.Forms.Label();
            this.lstLista = new System.Windows.Forms.ListBox();
            this.pbBarraMarquee = new ProgressODoom.DualProgressBar();
            this.plainBackgroundPainter1 = new ProgressODoom.PlainBackgroundPainter();
            this.gradientGlossPainter1 = new ProgressODoom.GradientGlossPainter();
            this.plainBorderPainter1 = new ProgressODoom.PlainBorderPainter();
            this.plainProgressPainter2 = new ProgressODoom.PlainProgressPainter();
            this.plainProgressPainter1 = new ProgressODoom.PlainProgressPainter();
            this.roundGlossPainter1 = new ProgressODoom.RoundGlossPainter();
            this.metalProgressPainter1 = new ProgressODoom.MetalProgressPainter();
            this.roundGlossPainter2 = new ProgressODoom.RoundGlossPainter();
            this.SuspendLayout();
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 9);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(128, 13);
            this.label1.TabIndex = 0;
            this.label1.Text = "Consola de actualización:";
            // 
            // lstLista
            // 
            this.lstLista.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstLista.FormattingEnabled = true;
            this.lstLista.Location = new System.Drawing.Point(15, 25);
            this.lstLista.Name = "lstLista";
            this.lstLista.Size = new System.Drawing.Size(444, 108);
            this.lstLista.TabIndex = 1;
            // 
            // pbBarraMarquee
            // 
            this.pbBarraMarquee.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.pbBarraMarquee.BackgroundPainter = this.plainBackgroundPainter1;
            this.pbBarraMarquee.BorderPainter = this.plainBorderPainter1;
            this.pbBarraMarquee.Location = new System.Drawing.Point(15, 140);
            this.pbBarraMarquee.MarqueePercentage = 20;
            this.pbBarraMarquee.MarqueeSpeed = 15;
            this.pbBarraMarquee.MarqueeStep = 2;
            this.pbBarraMarquee.MasterMaximum = 100;
            this.pbBarraMarquee.MasterPainter = this.plainProgressPainter2;
            this.pbBarraMarquee.MasterProgressPadding = 0;
            this.pbBarraMarquee.MasterValue = 0;
            this.pbBarraMarquee.Maximum = 100;
            this.pbBarraMarquee.Minimum = 0;
            this.pbBarraMarquee.Name = "pbBarraMarquee";
            this.pbBarraMarquee.PaintMasterFirst = true;
            this.pbBarraMarquee.ProgressPadding = 2;
            this.pbBarraMarquee.ProgressPainter = this.plainProgressPainter1;
            this.pbBarraMarquee.ProgressType = ProgressODoom.ProgressType.MarqueeBounce;
            this.pbBarraMarquee.ShowPercentage = false;
            this.pbBarraMarquee.Size = new System.Drawing.Size(444, 20);
            this.pbBarraMarquee.TabIndex = 0;
            this.pbBarraMarquee.Value = 0;
            // 
            // plainBackgroundPainter1
            // 
            this.plainBackgroundPainter1.Color = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.plainBackgroundPainter1.GlossPainter = this.gradientGlossPainter1;
            // 
            // gradientGlossPainter1
            // 
            this.gradientGlossPainter1.AlphaHigh = 240;
            this.gradientGlossPainter1.AlphaLow = 0;
            this.gradientGlossPainter1.Angle = 90F;
            this.gradientGlossPainter1.Color = System.Drawing.Color.White;
            this.gradientGlossPainter1.PercentageCovered = 50;
            this.gradientGlossPainter1.Style = ProgressODoom.GlossStyle.Top;
            this.gradientGlossPainter1.Successor = null;
            // 
            // plainBorderPainter1
            // 
            this.plainBorderPainter1.Color = System.Drawing.Color.Black;
            this.plainBorderPainter1.RoundedCorners = true;
            this.plainBorderPainter1.Style = ProgressODoom.PlainBorderPainter.PlainBorderStyle.Flat;
            // 
            // plainProgressPainter2
            // 
            this.plainProgressPainter2.Color = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(192)))), ((int)(((byte)(192)))));
            this.plainProgressPainter2.GlossPainter = this.gradientGlossPainter1;
            this.plainProgressPainter2.LeadingEdge = System.Drawing.Color.Transparent;
            this.plainProgressPainter2.ProgressBorderPainter = null;
            // 
            // plainProgressPainter1
            // 
            this.plainProgressPainter1.Color = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(128)))), ((int)(((byte)(128)))));
            this.plainProgressPainter1.GlossPainter = this.roundGlossPainter1;
            this.plainProgressPainter1.LeadingEdge = System.Drawing.Color.Transparent;
            this.plainProgressPainter1.ProgressBorderPainter = this.plainBorderPainter1;
            // 
            // roundGlossPainter1
            // 
            this.roundGlossPainter1.AlphaHigh = 240;
            this.roundGlossPainter1.AlphaLow = 0;
            this.roundGlossPainter1.Color = System.Drawing.Color.FromArgb(((int)(((byte)(192)))), ((int)(((byte)(0)))), ((int)(((byte)(0)))));
            this.roundGlossPainter1.Style = ProgressODoom.GlossStyle.Both;
            this.roundGlossPainter1.Successor = null;
            this.roundGlossPainter1.TaperHeight = 4;
            // 
            // metalProgressPainter1
            // 
            this.metalProgressPainter1.Color = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(192)))), ((int)(((byte)(128)))));
            this.metalProgressPainter1.GlossPainter = null;
            this.metalProgressPainter1.Highlight = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(255)))), ((int)(((byte)(192)))));
            this.metalProgressPainter1.ProgressBorderPainter = this.plainBorderPainter1;
            // 
            // roundGlossPainter2
            // 
            this.roundGlossPainter2.AlphaHigh = 150;
            this.roundGlossPainter2.AlphaLow = 0;
            this.roundGlossPainter2.Color = System.Drawing.Color.Maroon;
            this.roundGlossPainter2.Style = ProgressODoom.GlossStyle.Bottom;
            this.roundGlossPainter2.Successor = this.gradientGlossPainter1;
            this.roundGlossPainter2.TaperHeight = 6;
            // 
            // AppUpdate
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 14);
            this.BackColor = System.Drawing.Color.WhiteSmoke;
            this.ClientSize = new System.Drawing.Size(475, 175);
            this.ControlBox = false;
            this.Controls.Add(this.pbBarraMarquee);
            this.Controls.Add(this.lstLista);
            this.Controls.Add(this.label1);
            this.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.MinimumSize = new System.Drawing.Size(483, 191);
            this.Name = "AppUpdate";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Actualizando...";
            this.Load += new System.EventHandler(this.AppUpdate_Load);
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ListBox lstLista;
        private ProgressODoom.DualProgressBar pbBarraMarquee;
        private ProgressODoom.PlainBackgroundPainter plainBackgroundPainter1;
        private ProgressODoom.GradientGlossPainter gradientGlossPainter1;
        private ProgressODoom.PlainBorderPainter plainBorderPainter1;
        private ProgressODoom.PlainProgressPainter plainProgressPainter2;
        private ProgressODoom.PlainProgressPainter plainProgressPainter1;
        private ProgressODoom.RoundGlossPainter roundGlossPainter1;
        private ProgressODoom.MetalProgressPainter metalProgressPainter1;
        private ProgressODoom.RoundGlossPainter roundGlossPainter2;
    }
}
