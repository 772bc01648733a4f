/*
 * Hosts a COM control in Windows Forms through AxHost, passing property reads and method calls to
 * the control's interface and passing the control's events on to .NET subscribers.
 * AttachInterfaces gets the interface into ocx. Every property and method checks ocx before
 * forwarding. CreateSink connects an event multicaster to the control's connection point, and
 * DetachSink disconnects it. Incoming events arrive through the internal Raise methods, which call
 * the delegates stored behind the three public events, each with its own argument class.
 */
using System;
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System.ComponentModel;
using System.Windows.Forms;
using AxHost = AxHostStandIn.AxHost;

namespace AxJalveVio
{
	/// <summary>
	/// The Clsid attribute and the base constructor give the same class id, which is how the base
	/// class identifies the control to create; DefaultEvent makes BaseEvent the designer's default
	/// event.
	/// </summary>
	[AxHost.ClsidAttribute("{287b48b3-80ca-4d0a-ae8e-f97a824ff279}")]
	[DefaultEvent("BaseEvent")]
	[DesignTimeVisible(true)]
	public class AxTallaRia : AxHost
	{

		public AxTallaRia() : base("287b48b3-80ca-4d0a-ae8e-f97a824ff279")
		{
		}

		/// <summary>
		/// The control's interface is null until AttachInterfaces succeeds, and each member checks
		/// it before forwarding.
		/// </summary>
		private JalveVio._TallaRia ocx;
		/// <summary>
		/// The sink object and the connection cookie are created by CreateSink, and DetachSink uses
		/// the cookie to disconnect.
		/// </summary>
		private AxTallaRiaEventMulticaster eventMulticaster;
		private AxHost.ConnectionPointCookie cookie;

		[DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
		[DispId(1745027082)]
		public virtual string VER
		{
			get
			{
				// This is the same guard as in every method: using the member before the control
				// exists throws InvalidActiveXStateException, which names the member and whether
				// it was a property get or a method call.
				if( ocx == null )
					throw new AxHost.InvalidActiveXStateException("VER", AxHost.ActiveXInvokeKind.PropertyGet);
				return ocx.VER;
			}
		}

		public event __TallaRia_KeyVoteEventHandler KeyVote
		{
			// Synchronized locks on this instance, so concurrent adds and removes on the event
			// cannot lose a handler.
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onKeyVote += value; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onKeyVote -= value; }
		}

		public event __TallaRia_KeyEventEventHandler KeyEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onKeyEvent += value; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onKeyEvent -= value; }
		}

		public event __TallaRia_BaseEventEventHandler BaseEvent
		{
			[MethodImpl(MethodImplOptions.Synchronized)]
			add { onBaseEvent += value; }
			[MethodImpl(MethodImplOptions.Synchronized)]
			remove { onBaseEvent -= value; }
		}

		public virtual void DemoOn(short iYes)
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("DemoOn", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.DemoOn( iYes);
		}

		public virtual void License(string sLicense)
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("License", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.License( sLicense);
		}

		public virtual void KeyCmd(short iD, short iMode, string sSetting)
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("KeyCmd", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.KeyCmd( iD, iMode, sSetting);
		}

		public virtual void BaseCmd(short iD, short iMode, string sSetting)
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("BaseCmd", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.BaseCmd( iD, iMode, sSetting);
		}

		public virtual void VoteMode(short iMode, string sSetting)
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("VoteMode", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.VoteMode( iMode, sSetting);
		}

		public virtual void VoteStop()
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("VoteStop", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.VoteStop();
		}

		public virtual void VoteStart()
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("VoteStart", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.VoteStart();
		}

		public virtual void VoteNew()
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("VoteNew", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.VoteNew();
		}

		public virtual void BaseConnect(string sPort, string sBase)
		{
			if( ocx == null )
				throw new AxHost.InvalidActiveXStateException("BaseConnect", AxHost.ActiveXInvokeKind.MethodInvoke);
			ocx.BaseConnect( sPort, sBase);
		}

		protected override void CreateSink() 
		{
			try 
			{
				// This reads ocx, so it relies on AttachInterfaces having set it; any exception is
				// caught and ignored, leaving the events unconnected.
				eventMulticaster = new AxTallaRiaEventMulticaster(this);
				cookie = new AxHost.ConnectionPointCookie(ocx, eventMulticaster, typeof(JalveVio.__TallaRia));
			}
			catch( Exception ) 
			{
			}
		}

		protected override void DetachSink() 
		{
			try 
			{
				// If CreateSink failed, cookie may be null and this call throws; the catch ignores
				// that.
				cookie.Disconnect();
			}
			catch( Exception ) 
			{
			}
		}

		protected override void AttachInterfaces() 
		{
			try 
			{
				// If the cast fails, the exception is ignored and ocx stays null, so later
				// property reads and method calls throw InvalidActiveXStateException.
				ocx = (JalveVio._TallaRia) GetOcx();
			}
			catch( Exception ) 
			{
			}
		}

		/// <summary>
		/// These handler lists sit behind the public events and are null while nothing is
		/// subscribed.
		/// </summary>
		private __TallaRia_KeyVoteEventHandler onKeyVote;
		private __TallaRia_KeyEventEventHandler onKeyEvent;
		private __TallaRia_BaseEventEventHandler onBaseEvent;

		/// <summary>
		/// Each Raise method hands sender and arguments to the matching handler list, and it does
		/// nothing when that list is null.
		/// </summary>
		internal void RaiseOnKeyVote(object sender, __TallaRia_KeyVoteEvent e)
		{
			if (onKeyVote != null) onKeyVote(sender, e);
		}

		internal void RaiseOnKeyEvent(object sender, __TallaRia_KeyEventEvent e)
		{
			if (onKeyEvent != null) onKeyEvent(sender, e);
		}

		internal void RaiseOnBaseEvent(object sender, __TallaRia_BaseEventEvent e)
		{
			if (onBaseEvent != null) onBaseEvent(sender, e);
		}
	}

	public delegate void __TallaRia_KeyVoteEventHandler(object sender, __TallaRia_KeyVoteEvent e);
	public delegate void __TallaRia_KeyEventEventHandler(object sender, __TallaRia_KeyEventEvent e);
	public delegate void __TallaRia_BaseEventEventHandler(object sender, __TallaRia_BaseEventEvent e);

	/// <summary>
	/// Each event argument class holds three public fields that its constructor sets in argument
	/// order; all three classes have this same shape.
	/// </summary>
	public class __TallaRia_KeyVoteEvent 
	{
		public short iD;

		public short iMode;

		public string sInfo;

		public __TallaRia_KeyVoteEvent(short iD, short iMode, string sInfo)
		{
			this.iD = iD;
			this.iMode = iMode;
			this.sInfo = sInfo;
		}
	}

	public class __TallaRia_KeyEventEvent 
	{
		public short iD;

		public short iMode;

		public string sInfo;

		public __TallaRia_KeyEventEvent(short iD, short iMode, string sInfo)
		{
			this.iD = iD;
			this.iMode = iMode;
			this.sInfo = sInfo;
		}
	}

	public class __TallaRia_BaseEventEvent 
	{
		public short iD;

		public short iMode;

		public string sInfo;

		public __TallaRia_BaseEventEvent(short iD, short iMode, string sInfo)
		{
			this.iD = iD;
			this.iMode = iMode;
			this.sInfo = sInfo;
		}
	}
}
