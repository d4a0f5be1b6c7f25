// Plain stand-in for the grid control: files (its own .cel format, XML, HTML, Excel).
namespace FlexCellStub
{
    using System;

    public partial class GridControl
    {
        public bool SaveFile(string strFileName) { return false; }

        public bool OpenFile(string strFileName) { return false; }

        public bool ExportToHTML(string Filename) { return false; }

        public bool ExportToXML(string Filename) { return false; }

        public bool ExportToExcel(string Filename, bool ExportFixedRow, bool ExportFixedCol) { return false; }

        public bool LoadFromXML(string strFileName) { return false; }
    }
}
