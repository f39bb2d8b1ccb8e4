// Layout of the drawing editor (DraftingDemo.Form1): a toolbar with Open and the object snaps, the
// Eyeshot model that holds the drawing, and a status bar.
namespace DraftingDemo
{
    partial class Form1
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null)) components.Dispose();
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.AbrirButton = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.SnapLabel = new System.Windows.Forms.ToolStripLabel();
            this.statusStrip1 = new System.Windows.Forms.StatusStrip();
            this.CoordLabel = new System.Windows.Forms.ToolStripStatusLabel();
            this.model1 = new devDept.Eyeshot.Model();
            this.toolStrip1.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.SuspendLayout();
            //
            // toolStrip1
            //
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.AbrirButton, this.toolStripSeparator1, this.SnapLabel });
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(800, 25);
            //
            // AbrirButton
            //
            this.AbrirButton.Name = "AbrirButton";
            this.AbrirButton.Text = "Abrir";
            this.AbrirButton.Click += new System.EventHandler(this.AbrirButton_Click);
            //
            // SnapLabel
            //
            this.SnapLabel.Name = "SnapLabel";
            this.SnapLabel.Text = "Referencia a objetos:";
            //
            // statusStrip1
            //
            this.statusStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] { this.CoordLabel });
            this.statusStrip1.Location = new System.Drawing.Point(0, 428);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new System.Drawing.Size(800, 22);
            //
            // CoordLabel
            //
            this.CoordLabel.Name = "CoordLabel";
            this.CoordLabel.Text = "";
            //
            // model1
            //
            this.model1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.model1.Name = "model1";
            this.model1.MouseMove += new System.Windows.Forms.MouseEventHandler(this.model1_MouseMove);
            //
            // Form1
            //
            this.ClientSize = new System.Drawing.Size(800, 450);
            this.Controls.Add(this.model1);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.toolStrip1);
            this.Name = "Form1";
            this.Text = "Editor de dibujo";
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        private System.Windows.Forms.ToolStrip toolStrip1;
        private System.Windows.Forms.ToolStripButton AbrirButton;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripLabel SnapLabel;
        private System.Windows.Forms.StatusStrip statusStrip1;
        private System.Windows.Forms.ToolStripStatusLabel CoordLabel;
        private devDept.Eyeshot.Model model1;
    }
}
