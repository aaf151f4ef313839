// Stand-in for the ActiveX host part of System.Windows.Forms.AxHost, which cannot host a control
// off Windows under Mono (no COM). It sits in namespace AxCyriTra so that AxRenlaLia : AxHost binds
// to it. It creates the control that its CLSID names from a managed class carrying that Guid (the
// control stand-in in this folder) and shows it as a child that fills the host.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using ComTypes = System.Runtime.InteropServices.ComTypes;

namespace AxCyriTra
{
	public class AxHost : Control, ISupportInitialize
	{
		private readonly Guid clsid;
		private object ocx;
		private bool initializing;

		public AxHost(string clsid)
		{
			this.clsid = new Guid(clsid);
		}

		public delegate void AboutBoxDelegate();

		public enum ActiveXInvokeKind { MethodInvoke, PropertyGet, PropertySet }

		public class InvalidActiveXStateException : Exception
		{
			public InvalidActiveXStateException(string name, ActiveXInvokeKind kind)
				: base(kind + " of " + name + " needs the ActiveX control, which is not created yet") { }
		}

		[AttributeUsage(AttributeTargets.Class)]
		public sealed class ClsidAttribute : Attribute
		{
			public ClsidAttribute(string clsid) { }
		}

		public class ConnectionPointCookie
		{
			private ComTypes.IConnectionPoint connectionPoint;
			private int cookie;

			public ConnectionPointCookie(object source, object sink, Type eventInterface)
			{
				var iid = eventInterface.GUID;
				((ComTypes.IConnectionPointContainer)source).FindConnectionPoint(ref iid, out connectionPoint);
				connectionPoint.Advise(sink, out cookie);
			}

			public void Disconnect()
			{
				connectionPoint?.Unadvise(cookie);
				connectionPoint = null;
			}
		}

		/// <summary>The saved control state; this host keeps it and the control keeps its defaults.</summary>
		[Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		public System.Windows.Forms.AxHost.State OcxState { get; set; }

		public new virtual bool Enabled
		{
			get { return base.Enabled; }
			set { base.Enabled = value; }
		}

		protected void SetAboutBoxDelegate(AboutBoxDelegate d) { }

		public void BeginInit() { initializing = true; }

		public void EndInit()
		{
			initializing = false;
			CreateOcx();
		}

		protected override void OnHandleCreated(EventArgs e)
		{
			base.OnHandleCreated(e);
			if (!initializing)
				CreateOcx();
		}

		private void CreateOcx()
		{
			if (ocx != null)
				return;
			var type = AppDomain.CurrentDomain.GetAssemblies().SelectMany(LoadableTypes)
				.First(t => t.GUID == clsid && t.IsClass && !t.IsImport);
			ocx = Activator.CreateInstance(type);
			AttachInterfaces();
			CreateSink();
			if (ocx is Control control)
			{
				control.Dock = DockStyle.Fill;
				Controls.Add(control);
			}
		}

		private static Type[] LoadableTypes(System.Reflection.Assembly assembly)
		{
			try { return assembly.GetTypes(); }
			catch (System.Reflection.ReflectionTypeLoadException e) { return e.Types.Where(t => t != null).ToArray(); }
		}

		protected virtual void AttachInterfaces() { }

		protected virtual void CreateSink() { }

		protected virtual void DetachSink() { }

		public object GetOcx() { return ocx; }

		protected bool PropsValid() { return ocx != null; }

		protected override void Dispose(bool disposing)
		{
			if (disposing && ocx != null)
				DetachSink();
			base.Dispose(disposing);
		}

		protected static Color GetColorFromOleColor(uint color) { return ColorTranslator.FromOle((int)color); }

		protected static uint GetOleColorFromColor(Color color) { return (uint)ColorTranslator.ToOle(color); }

		protected static object GetIFontFromFont(Font font) { return font == null ? null : new Stubs.FontDisp(font); }

		protected static Font GetFontFromIFont(object font) { return ((Stubs.FontDisp)font)?.Font; }

		protected static Image GetPictureFromIPicture(object picture) { return ((Stubs.PictureDisp)picture)?.Image; }
	}
}
