using System.Drawing;
using System.Windows.Forms;

namespace gplib
{
    public class msgwaiting : System.Windows.Forms.Form
    {
        internal System.Windows.Forms.Label lab_waitingmsg;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.Label lab_processing;

        public msgwaiting()
        {
            InitializeComponent();
        }

        // フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                if (disposing && components != null)
                {
                    components.Dispose();
                }
            }
            finally
            {
                base.Dispose(disposing);
            }
        }

        // Windows フォーム デザイナーで必要です。
        private System.ComponentModel.IContainer components;

        // メモ : 以下のプロシージャは Windows フォーム デザイナーで必要です。
        // Windows フォーム デザイナーを使用して変更できます。
        // コード エディターを使って変更しないでください。
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.lab_waitingmsg = new System.Windows.Forms.Label();
            Panel1 = new System.Windows.Forms.Panel();
            lab_processing = new System.Windows.Forms.Label();
            Panel1.SuspendLayout();
            this.SuspendLayout();
            // 
            // lab_waitingmsg
            // 
            this.lab_waitingmsg.AutoSize = true;
            this.lab_waitingmsg.Font = new System.Drawing.Font("MS UI Gothic", 14.25f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            this.lab_waitingmsg.Location = new System.Drawing.Point(33, 46);
            this.lab_waitingmsg.Name = "lab_waitingmsg";
            this.lab_waitingmsg.Size = new System.Drawing.Size(190, 19);
            this.lab_waitingmsg.TabIndex = 0;
            this.lab_waitingmsg.Text = "しばらくお待ちください。";
            // 
            // Panel1
            // 
            Panel1.BackColor = System.Drawing.Color.FromArgb(192, 255, 192);
            Panel1.BorderStyle = BorderStyle.Fixed3D;
            Panel1.Controls.Add(lab_processing);
            Panel1.Location = new System.Drawing.Point(5, 6);
            Panel1.Name = "Panel1";
            Panel1.Size = new System.Drawing.Size(252, 35);
            Panel1.TabIndex = 1;
            // 
            // lab_processing
            // 
            lab_processing.Font = new System.Drawing.Font("MS UI Gothic", 12f, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
            lab_processing.Location = new System.Drawing.Point(5, 7);
            lab_processing.Name = "lab_processing";
            lab_processing.Size = new System.Drawing.Size(240, 19);
            lab_processing.TabIndex = 1;
            lab_processing.Text = "処理名称";
            // 
            // msgWaiting
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6f, 12f);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(262, 71);
            this.ControlBox = false;
            this.Controls.Add(this.Panel1);
            this.Controls.Add(this.lab_waitingmsg);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Name = "msgwaiting";
            Panel1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
    }
}
