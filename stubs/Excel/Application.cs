// Stands in for Excel automation (Microsoft.Office.Interop.Excel), since Excel is not on this machine:
// the Excel application, made by CreateObject("Excel.Application") or New Excel.Application.
// Workbooks are real .xlsx files read and written by ClosedXML. Excel cannot be shown here, so a new
// workbook in an Application made Visible is saved instead where the user can open it:
// ~/Documents/Excel-yyyyMMdd-HHmmss-fff.xlsx (saved again each time Visible or UserControl is set to True).
using System;
using System.Collections.Generic;
using System.IO;
using System.Runtime.InteropServices;

namespace Microsoft.Office.Interop.Excel
{
    [ComVisible(true)]
    [ProgId("Excel.Application")]
    public class Application
    {
        private bool _visible;
        private bool _userControl;
        internal readonly List<Workbook> Open = new List<Workbook>();

        public Application()
        {
            Workbooks = new Workbooks(this);
        }

        public Workbooks Workbooks { get; }

        public bool Visible
        {
            get { return _visible; }
            set { _visible = value; if (value) SaveShown(); }
        }

        public bool UserControl
        {
            get { return _userControl; }
            set { _userControl = value; if (value) SaveShown(); }
        }

        public void Quit()
        {
            foreach (var wb in Open.ToArray()) wb.Close();
        }

        // What Excel would show is saved instead; workbooks opened from a file already are one.
        private void SaveShown()
        {
            if (!_visible) return;
            foreach (var wb in Open)
            {
                if (!wb.IsNew) continue;
                if (wb.Path == null)
                {
                    string dir = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "Documents");
                    Directory.CreateDirectory(dir);
                    wb.Path = System.IO.Path.Combine(dir, "Excel-" + DateTime.Now.ToString("yyyyMMdd-HHmmss-fff") + ".xlsx");
                }
                wb.Xl.SaveAs(wb.Path);
            }
        }
    }
}
