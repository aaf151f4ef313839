// Stand-in for the print button of Mono's System.Windows.Forms.PrintPreviewDialog, which only writes
// "do print here" to the console, and whose preview leaves the document's PrintController on its
// preview controller. It sits in the example program's root namespace, so that
// frmMain's PrintPreviewDialog binds to it before the type that the Imports bring; printing from the
// preview then prints the document. Where the toolbar is not Mono's ToolBar it adds nothing.
using System.Linq;
using System.Windows.Forms;

namespace RenlaLiaActiveX_VBNET
{
	public class PrintPreviewDialog : System.Windows.Forms.PrintPreviewDialog
	{
		public PrintPreviewDialog()
		{
			foreach (var toolBar in Controls.OfType<ToolBar>())
				toolBar.ButtonClick += (sender, e) =>
				{
					if (e.Button.Tag is int tag && tag == 0) // Mono's print button
					{
						Document.PrintController = new System.Drawing.Printing.StandardPrintController();
						Document.Print();
					}
				};
		}
	}
}
