using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Security.Principal;
using System.Windows.Forms;
using Conversions = Microsoft.VisualBasic.CompilerServices.Conversions;
using Environment = System.Environment;
using ProjectData = Microsoft.VisualBasic.CompilerServices.ProjectData;

namespace IXRERIA.ExcelManager
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class frmExcelManager : Form
    {
        public frmExcelManager()
        {
            Activated += new EventHandler(frmExcelManager_Activated);
            Shown += new EventHandler(frmExcelManager_Shown);
            VisibleChanged += new EventHandler(frmExcelManager_VisibleChanged);

            InitializeComponent();
        }

        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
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

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmExcelManager));
            ButtonRestore = new Button();
            ButtonClose = new Button();
            ButtonKillExcel = new Button();
            SuspendLayout();
            // 
            // ButtonRestore
            // 
            ButtonRestore.Location = new System.Drawing.Point(13, 13);
            ButtonRestore.Name = "ButtonRestore";
            ButtonRestore.Size = new System.Drawing.Size(175, 23);
            ButtonRestore.TabIndex = 0;
            ButtonRestore.Text = "&Restore Excel";
            ButtonRestore.UseVisualStyleBackColor = true;
            // 
            // ButtonClose
            // 
            ButtonClose.DialogResult = DialogResult.Cancel;
            ButtonClose.Location = new System.Drawing.Point(12, 78);
            ButtonClose.Name = "ButtonClose";
            ButtonClose.Size = new System.Drawing.Size(175, 23);
            ButtonClose.TabIndex = 1;
            ButtonClose.Text = "&Close";
            ButtonClose.UseVisualStyleBackColor = true;
            // 
            // ButtonKillExcel
            // 
            ButtonKillExcel.Location = new System.Drawing.Point(13, 43);
            ButtonKillExcel.Name = "ButtonKillExcel";
            ButtonKillExcel.Size = new System.Drawing.Size(175, 23);
            ButtonKillExcel.TabIndex = 2;
            ButtonKillExcel.Text = "&Kill\\Terminate Excel from RAM (no save!)";
            ButtonKillExcel.UseVisualStyleBackColor = true;
            // 
            // frmExcelManager
            // 
            AcceptButton = ButtonRestore;
            AutoScaleDimensions = new System.Drawing.SizeF(6.0f, 13.0f);
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = Color.White;
            CancelButton = ButtonClose;
            ClientSize = new System.Drawing.Size(204, 113);
            Controls.Add(ButtonKillExcel);
            Controls.Add(ButtonClose);
            Controls.Add(ButtonRestore);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            Icon = (Icon)resources.GetObject("$this.Icon");
            MaximizeBox = false;
            Name = "frmExcelManager";
            Text = "Excel Manager";
            TopMost = true;
            WindowState = FormWindowState.Minimized;
            ResumeLayout(false);
        }

        internal virtual Button ButtonRestore
        {
            get
            {
                return _ButtonRestore;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = ButtonRestore_Click;
                if (_ButtonRestore != null)
                {
                    _ButtonRestore.Click -= value2;
                }

                _ButtonRestore = value;
                if (_ButtonRestore != null)
                {
                    _ButtonRestore.Click += value2;
                }
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("ButtonRestore")]
        private Button _ButtonRestore;

        internal virtual Button ButtonClose
        {
            get
            {
                return _ButtonClose;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = ButtonClose_Click;
                if (_ButtonClose != null)
                {
                    _ButtonClose.Click -= value2;
                }

                _ButtonClose = value;
                if (_ButtonClose != null)
                {
                    _ButtonClose.Click += value2;
                }
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("ButtonClose")]
        private Button _ButtonClose;

        private void ButtonClose_Click(object sender, EventArgs e)
        {
            Close();
        }

        private void ButtonRestore_Click(object sender, EventArgs e)
        {
            RestoreExcel();
        }

        private void KillExcel()
        {
            var msgboxResult = Interaction.MsgBox("Force Abort\\Terminate all Excel processes?" + "\r\n\r\n" + "Forced Abort\\Terminate all Excel processes can cause serious errors caused by unaccomplished and terminated processes" + "\r\n\r\n" + "It is recommended to have a current backup of all open Excel files before forcing their closure", MsgBoxStyle.OkCancel | MsgBoxStyle.Critical | MsgBoxStyle.Question | MsgBoxStyle.DefaultButton2);
            if (msgboxResult == MsgBoxResult.Ok)
            {
                try
                {
                    var myprocesslist = Process.GetProcesses().Where(p => p.ProcessName.ToLower().StartsWith("microsoft excel") || p.ProcessName.ToLower().EndsWith("excel")).ToList();
                    var loopTo = checked((uint)(myprocesslist.Count - 1));
                    for (uint i = 0U; i <= loopTo; i++)
                    {
                        try
                        {
                            if (myprocesslist[Convert.ToInt32(i)].SessionId == Process.GetCurrentProcess().SessionId)
                                Interaction.Shell("taskkill /f /pid " + myprocesslist[Convert.ToInt32(i)].Id, AppWinStyle.Hide, true, -1);
                        }
                        catch (Exception ex)
                        {
                            ProjectData.SetProjectError(ex);
                            Debug.Write(ex.Message);
                            ProjectData.ClearProjectError();
                        }
                    }
                }
                catch (Exception ex)
                {
                    ProjectData.SetProjectError(ex);
                    Debug.Print(ex.Message);
                    ProjectData.ClearProjectError();
                }
            }
        }

        private void ButtonKillExcel_Click(object sender, EventArgs e)
        {
            KillExcel();
        }

        internal virtual Button ButtonKillExcel
        {
            get
            {
                return _ButtonKillExcel;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler value2 = ButtonKillExcel_Click;
                if (_ButtonKillExcel != null)
                {
                    _ButtonKillExcel.Click -= value2;
                }

                _ButtonKillExcel = value;
                if (_ButtonKillExcel != null)
                {
                    _ButtonKillExcel.Click += value2;
                }
            }
        }

        [DebuggerBrowsable(DebuggerBrowsableState.Never)]
        [AccessedThroughProperty("ButtonKillExcel")]
        private Button _ButtonKillExcel;

        private void RestoreExcel()
        {
            modExcelApp.OpenExcel();
        }

        private void frmExcelManager_Activated(object sender, EventArgs e)
        {
            Debug.WriteLine("Act");
        }

        private void frmExcelManager_Shown(object sender, EventArgs e)
        {
            Debug.WriteLine("Show");
        }

        private void frmExcelManager_VisibleChanged(object sender, EventArgs e)
        {
            Debug.WriteLine("vis");
        }
    }
}
