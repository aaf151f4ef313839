namespace AxCyriTra
{
	/// <summary>
	/// Arguments of the control's mouse events, passed on as the control gives them: Button 1 left,
	/// 2 right, 4 middle; Shift 1 Shift, 2 Ctrl, 4 Alt; x and y in pixels.
	/// </summary>
	public delegate void _IWizEvents_MouseMoveEventHandler(object sender, _IWizEvents_MouseMoveEvent e);

	public class _IWizEvents_MouseMoveEvent
	{
		public int button;
		public int shift;
		public int x;
		public int y;

		public _IWizEvents_MouseMoveEvent(int button, int shift, int x, int y)
		{
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
	}

	public delegate void _IWizEvents_MouseDownEventHandler(object sender, _IWizEvents_MouseDownEvent e);

	public class _IWizEvents_MouseDownEvent
	{
		public int button;
		public int shift;
		public int x;
		public int y;

		public _IWizEvents_MouseDownEvent(int button, int shift, int x, int y)
		{
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
	}

	public delegate void _IWizEvents_MouseUpEventHandler(object sender, _IWizEvents_MouseUpEvent e);

	public class _IWizEvents_MouseUpEvent
	{
		public int button;
		public int shift;
		public int x;
		public int y;

		public _IWizEvents_MouseUpEvent(int button, int shift, int x, int y)
		{
			this.button = button;
			this.shift = shift;
			this.x = x;
			this.y = y;
		}
	}
}
