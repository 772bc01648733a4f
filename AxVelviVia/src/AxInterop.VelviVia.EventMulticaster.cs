namespace AxVelviVia {
    public class AxObrezoSMSControlEventMulticaster : VelviVia.__ObrezoSMSControl {
        private AxObrezoSMSControl parent;

        public AxObrezoSMSControlEventMulticaster(AxObrezoSMSControl parent) {
            this.parent = parent;
        }

        public virtual void ReceiveMsg() {
            System.EventArgs e = new System.EventArgs();
            // Sender is parent, so handlers see the host wrapper, not this object.
            parent.RaiseOnReceiveMsg(parent, e);
        }
    }
}
