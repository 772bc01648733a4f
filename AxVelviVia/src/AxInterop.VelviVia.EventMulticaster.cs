/*
 * Implements VelviVia.__ObrezoSMSControl so that each ReceiveMsg call is passed on to the parent's
 * RaiseOnReceiveMsg.
 */
namespace AxVelviVia {
    public class AxObrezoSMSControlEventMulticaster : VelviVia.__ObrezoSMSControl {
        private AxObrezoSMSControl parent;

        public AxObrezoSMSControlEventMulticaster(AxObrezoSMSControl parent) {
            this.parent = parent;
        }

        public virtual void ReceiveMsg() {
            // The parent is passed as sender, along with new, empty EventArgs.
            parent.RaiseOnReceiveMsg(parent, new System.EventArgs());
        }
    }
}
