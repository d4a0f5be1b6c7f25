// Plain stand-in for the grid control: printing and print preview.
namespace FlexCellStub
{
    using System;

    public partial class GridControl
    {
        public void DirectPrint(object PageNo) { }

        public void PrintPreview(object Zoom) { }
    }
}
