using System;

namespace Stubs
{
	public partial class RenlaLiaControl
	{
		public bool SaveAs(string fileName, int zoomPercent = 100) { throw new NotImplementedException(); }
		public object GetStream(int zoomPercent = 100) { throw new NotImplementedException(); }
		public bool CopyToClipboard() { throw new NotImplementedException(); }
		public bool CopyToClipboardAsWMF() { throw new NotImplementedException(); }
		public bool Verify(string Barcode = "") { throw new NotImplementedException(); }
		public bool SaveProperties(string progName) { throw new NotImplementedException(); }
		public bool LoadProperties(string progName) { throw new NotImplementedException(); }
	}
}
