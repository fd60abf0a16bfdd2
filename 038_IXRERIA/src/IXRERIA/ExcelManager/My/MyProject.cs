using Microsoft.VisualBasic.ApplicationServices;

namespace IXRERIA.ExcelManager.My
{
    /// <summary>The My.MyProject.Application that modExcelApp reads (the VB My template, written in C#).</summary>
    internal static class MyProject
    {
        internal static ApplicationBase Application { get; } = new ApplicationBase();
    }
}
