/*
 * Shows report text in a rich text box that fills the form. The text comes either from the
 * constructor argument or from a Unicode plain-text file loaded by LoadFiles, which replaces it.
 */
using System;
using System.Windows.Forms;
using IXRERIA.LANG.Language;
using Microsoft.VisualBasic;

namespace IXRERIA.Utilities
{
    public partial class frmReport
    {
        public frmReport(string StrTxt)
        {
            // This call is required by the Windows Form Designer.
            InitializeComponent();
            RichTextBox1.Text = StrTxt;
            Text = ModLang.TXT(Text);
        }

        public void LoadFiles(string fileName)
        {
            try
            {
                RichTextBox1.LoadFile(fileName, RichTextBoxStreamType.UnicodePlainText);
            }
            catch (Exception ex)
            {
                // The error is shown to the user, and the box keeps whatever text it held before.
                Interaction.MsgBox(ex);
            }
        }
    }
}
