/*
 * Wraps a COM control object in a Windows Forms host class and forwards each method and property
 * to the control instance held in ocx. The host first calls AttachInterfaces to get and cast that
 * instance. It then calls CreateSink to connect the control's event interface to a multicaster,
 * and DetachSink later disconnects it. Every forwarding member checks ocx first and throws
 * InvalidActiveXStateException, naming itself and the kind of access, when no control is attached.
 * Incoming control events reach callers through the ReceiveMsg event, which RaiseOnReceiveMsg
 * raises.
 */
using System;
using System.Runtime.InteropServices;
using System.ComponentModel;
using System.Windows.Forms;
using AxHost = AxHostStandIn.AxHost;

namespace AxVelviVia {
	[ClsidAttribute("{b0b25446-7656-456c-8d3c-60a0ac6eac49}")]
	[DefaultEvent("ReceiveMsg")]
	[DesignTimeVisibleAttribute(true)]
	public class AxObrezoSMSControl : AxHost {
		/// <summary>
		/// Typed reference to the hosted control. It stays null until AttachInterfaces succeeds,
		/// and every forwarding member depends on it.
		/// </summary>
		private VelviVia._ObrezoSMSControl ocx;
		private AxObrezoSMSControlEventMulticaster eventMulticaster;
		/// <summary>
		/// Connection handle returned when the event sink is attached; DetachSink needs it to
		/// disconnect.
		/// </summary>
		private AxHost.ConnectionPointCookie cookie;

		/// <summary>
		/// The GUID string matches the ClsidAttribute above, so the host creates the class that
		/// attribute declares. The about box delegate points at CtlShowAboutBox, which throws if
		/// the control is not yet attached.
		/// </summary>
		public AxObrezoSMSControl() : base("b0b25446-7656-456c-8d3c-60a0ac6eac49") {
			SetAboutBoxDelegate(new AboutBoxDelegate(CtlShowAboutBox));
		}

		#region Methods
		/// <summary>
		/// The argument is passed by reference, so the control may replace str as well as return a
		/// result.
		/// </summary>
		public virtual object UTF8(ref object str) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("UTF8", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.UTF8(ref str);
		}

		/// <summary>
		/// oA, msg and timeStamp are outputs the control fills for the message chosen by index. The
		/// short returned is the control's own status, passed through unchanged.
		/// </summary>
		public virtual short ReadMsgForIndex(ref string oA, ref string msg, ref string timeStamp, string index) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("ReadMsgForIndex", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.ReadMsgForIndex(ref oA, ref msg, ref timeStamp, index);
		}

		public virtual short OpenCom() {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("OpenCom", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.OpenCom();
		}

		public virtual string ATCommand(ref string aTCmd) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("ATCommand", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.ATCommand(ref aTCmd);
		}

		public virtual short CloseCom() {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("CloseCom", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.CloseCom();
		}

		/// <summary>
		/// index goes by reference, so any value the control writes back is visible to the caller
		/// after the call.
		/// </summary>
		public virtual short DelMsgForIndex(ref string index) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("DelMsgForIndex", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.DelMsgForIndex(ref index);
		}

		public virtual short SendWapPush(string phoneNo, string subject, string url) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("SendWapPush", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.SendWapPush(phoneNo, subject, url);
		}

		public virtual short SendMsg(string phoneNo, string msg) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("SendMsg", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.SendMsg(phoneNo, msg);
		}

		/// <summary>
		/// Fills the same three outputs as ReadMsgForIndex but takes no index, so the control
		/// chooses which message to read.
		/// </summary>
		public virtual short ReadMsg(ref string oA, ref string msg, ref string timeStamp) {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("ReadMsg", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			return ocx.ReadMsg(ref oA, ref msg, ref timeStamp);
		}

		public virtual void CtlShowAboutBox() {
			if ( ocx == null ) {
				throw new AxHost.InvalidActiveXStateException("CtlShowAboutBox", AxHost.ActiveXInvokeKind.MethodInvoke);
			}
			ocx.ShowAboutBox();
		}

		/// <summary>
		/// Marked Hidden, so designer serialization never writes the value into form code, and it
		/// has to be set at run time once the control is attached.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027079)]
		public virtual bool CtlEnabled {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("CtlEnabled", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Enabled;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("CtlEnabled", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Enabled = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027078)]
		public virtual bool IsFlash {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("IsFlash", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IsFlash;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("IsFlash", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.IsFlash = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027077)]
		public virtual bool isStatusReport {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("isStatusReport", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.isStatusReport;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("isStatusReport", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.isStatusReport = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027076)]
		public virtual short CommPort {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("CommPort", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CommPort;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("CommPort", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.CommPort = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027075)]
		public virtual string CenterNo {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("CenterNo", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.CenterNo;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("CenterNo", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.CenterNo = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027074)]
		public virtual string Settings {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("Settings", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.Settings;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("Settings", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.Settings = value;
			}
		}

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027073)]
		public virtual bool AutoDelMsg {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("AutoDelMsg", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.AutoDelMsg;
			}
			set {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("AutoDelMsg", AxHost.ActiveXInvokeKind.PropertySet);
				}
				ocx.AutoDelMsg = value;
			}
		}

		/// <summary>
		/// Read-only, with no setter, so only the control can report whether it is open.
		/// </summary>
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027072)]
		public virtual bool IsOpen {
			get {
				if ( ocx == null ) {
					throw new AxHost.InvalidActiveXStateException("IsOpen", AxHost.ActiveXInvokeKind.PropertyGet);
				}
				return ocx.IsOpen;
			}
		}
		#endregion

		#region Events

		#region Event Interface
		/// <summary>
		/// Named in DefaultEvent. The only code shown that raises it is RaiseOnReceiveMsg.
		/// </summary>
		public event EventHandler ReceiveMsg;

		#endregion

		#endregion

		#region Helper functions

		/// <summary>
		/// Creates the multicaster bound to this wrapper and connects it to the control's event
		/// interface. Any failure is swallowed, which leaves events unconnected and cookie possibly
		/// null.
		/// </summary>
		protected override void CreateSink() {
			try {
				eventMulticaster = new AxObrezoSMSControlEventMulticaster(this);
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(VelviVia.__ObrezoSMSControl));
			} catch (Exception) {
			}
		}

		/// <summary>
		/// Exceptions are swallowed, including the one raised when cookie is null because
		/// CreateSink failed.
		/// </summary>
		protected override void DetachSink() {
			try {
				cookie.Disconnect();
			} catch (Exception) {
			}
		}

		/// <summary>
		/// If GetOcx fails, or returns an object that does not implement the interface, the
		/// exception is swallowed and ocx stays null. Later calls then throw
		/// InvalidActiveXStateException.
		/// </summary>
		protected override void AttachInterfaces() {
			try {
				ocx = (VelviVia._ObrezoSMSControl) GetOcx();
			} catch (Exception) {
			}
		}
		/// <summary>
		/// Internal, so only code in this assembly can raise ReceiveMsg. When no handler is
		/// subscribed the call does nothing. Sender and args are passed on as given, not replaced
		/// by this wrapper.
		/// </summary>
		internal void RaiseOnReceiveMsg(object sender, EventArgs e) {
			if (ReceiveMsg != null) ReceiveMsg(sender, e);
		}
		#endregion
	}
}
